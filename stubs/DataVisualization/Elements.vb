' Stand-in for System.Windows.Forms.DataVisualization.Charting (Mono ships only a shell of it):
' the chart elements and collections that ResultForm uses, and nothing more.
Namespace System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' Defines the chart elements and their collections. Adding an element to a chart collection
    ''' hands it the owning chart, and Series.Enabled and point adds or clears invalidate that
    ''' chart. The chart then redraws from the current values.
    ''' </summary>
    Public Enum SeriesChartType
        Line
        StackedArea
        Pie
    End Enum

    Public Enum ChartImageFormat
        Jpeg
    End Enum

    Public Class ChartNamedElement
        Public Property Name As String = ""
        ''' <summary>The chart that holds the element, set when it is added; changes to it redraw that chart.</summary>
        Friend Property Chart As Chart
    End Class

    ''' <summary>Items by index and by name; adding or clearing redraws the owner chart.</summary>
    Public Class ChartNamedElementCollection(Of T As {ChartNamedElement, New})
        Inherits Collection(Of T)

        Private ReadOnly Owner As Chart

        Friend Sub New(owner As Chart)
            Me.Owner = owner
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                For Each element As T In Me
                    If element.Name = name Then Return element
                Next
                Throw New ArgumentException("No chart element named " & name)
            End Get
        End Property

        ''' <summary>
        ''' Duplicate names are accepted, and Item(name) returns the first match. The framework
        ''' collection rejects a name already in use.
        ''' </summary>
        Public Overloads Function Add(name As String) As T
            Dim element As New T With {.Name = name}
            Add(element)
            Return element
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            item.Chart = Owner
            MyBase.InsertItem(index, item)
            Owner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Owner.Invalidate()
        End Sub
    End Class

    Public Class Legend
        Inherits ChartNamedElement
    End Class

    Public Class Title
        Inherits ChartNamedElement
    End Class

    Public Class ElementPosition
        Public Property Auto As Boolean = True
        ''' <summary>Width and Height are percentages of the chart's size.</summary>
        Public Property Width As Single = 100
        Public Property Height As Single = 100
    End Class

    Public Class LabelStyle
        Public Property Font As Font = Control.DefaultFont
    End Class

    Public Class Axis
        ''' <summary>NaN takes the bound from the data.</summary>
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property Title As String = ""
        Public Property TitleFont As Font = Control.DefaultFont
        Public Property LabelStyle As New LabelStyle
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement

        Public Property Position As New ElementPosition
        Public Property AxisX As New Axis
        Public Property AxisY As New Axis

        ''' <summary>The ranges are worked out from the points each time the chart is drawn.</summary>
        Public Sub RecalculateAxesScale()
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub
    End Class

    Public Class DataPoint
        ''' <summary>A text X is kept as AxisLabel, with the point's position as XValue.</summary>
        Public Property XValue As Double
        Public Property YValues As Double() = {0}
        Public Property AxisLabel As String = ""
        Public Property Color As Color = Color.Empty
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Private ReadOnly Owner As Series

        Friend Sub New(owner As Series)
            Me.Owner = owner
        End Sub

        Public Function AddXY(xValue As Object, yValue As Double) As Integer
            Dim point As New DataPoint With {.YValues = {yValue}}
            If TypeOf xValue Is String Then
                point.AxisLabel = CStr(xValue)
                point.XValue = Count + 1
            Else
                point.XValue = CDbl(xValue)
            End If
            Add(point)
            Return Count - 1
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As DataPoint)
            MyBase.InsertItem(index, item)
            Owner.Redraw()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Owner.Redraw()
        End Sub
    End Class

    Public Class Series
        Inherits ChartNamedElement

        Private EnabledValue As Boolean = True
        Private ReadOnly CustomProperties As New Dictionary(Of String, String)

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub

        Public Sub New(name As String)
            Me.New()
            Me.Name = name
        End Sub

        Public ReadOnly Property Points As DataPointCollection
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        Public Property BorderWidth As Integer = 1
        Public Property Color As Color = Color.Empty
        Public Property IsVisibleInLegend As Boolean = True
        Public Property LabelToolTip As String = ""

        Public Property Enabled As Boolean
            Get
                Return EnabledValue
            End Get
            Set(value As Boolean)
                EnabledValue = value
                Redraw()
            End Set
        End Property

        ''' <summary>Custom properties such as PieLabelStyle, kept by name.</summary>
        Default Public Property Item(name As String) As String
            Get
                Dim value As String = Nothing
                CustomProperties.TryGetValue(name, value)
                Return value
            End Get
            Set(value As String)
                CustomProperties(name) = value
            End Set
        End Property

        Friend Sub Redraw()
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub
    End Class

End Namespace
