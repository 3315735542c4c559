' Stand-in for the chart library (System.Windows.Forms.DataVisualization): the chart elements the
' program sets. Written from the program's calls only; see README.md.
Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Column
        Line
        StackedBar
        StackedBar100
    End Enum

    Public Enum ChartValueType
        Auto
        [String]
        Time
    End Enum

    Public Enum ScrollBarButtonStyles
        None
        All
    End Enum

    Public Enum ChartImageFormat
        Jpeg
        Png
    End Enum

    Public Class ChartArea
        Friend Chart As Chart
        Private _backColor As Color
        Public Property Name As String
        Public ReadOnly Property AxisX As Axis
        Public ReadOnly Property AxisY As Axis

        Public Sub New()
            AxisX = New Axis(Me)
            AxisY = New Axis(Me)
        End Sub

        Public Sub New(name As String)
            Me.New()
            Me.Name = name
        End Sub

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value
                Changed()
            End Set
        End Property

        Friend Sub Changed()
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub
    End Class

    ''' <summary>An axis; NaN in Maximum or Minimum means the range follows the data.</summary>
    Public Class Axis
        Private ReadOnly area As ChartArea
        Private _maximum As Double = Double.NaN
        Private _minimum As Double = Double.NaN
        ''' <summary>
        ''' Interval is stored but never read by the drawing in this stub, unlike the library, where
        ''' it spaces the labels and gridlines.
        ''' </summary>
        Public Property Interval As Double
        ''' <summary>
        ''' ScaleView and ScrollBar only keep what is set: this stub never zooms or scrolls, while
        ''' the library's axis does both.
        ''' </summary>
        Public ReadOnly Property ScaleView As New AxisScaleView
        Public ReadOnly Property ScrollBar As New AxisScrollBar

        Friend Sub New(area As ChartArea)
            Me.area = area
        End Sub

        Public Property Maximum As Double
            Get
                Return _maximum
            End Get
            Set(value As Double)
                _maximum = value
                area.Changed()
            End Set
        End Property

        Public Property Minimum As Double
            Get
                Return _minimum
            End Get
            Set(value As Double)
                _minimum = value
                area.Changed()
            End Set
        End Property
    End Class

    Public Class AxisScaleView
        Public Property SmallScrollSize As Double
        Public Property Position As Double
        Public Property Size As Double
    End Class

    Public Class AxisScrollBar
        Public Property Size As Double
        Public Property ButtonStyle As ScrollBarButtonStyles
        Public Property IsPositionedInside As Boolean
        Public Property BackColor As Color
        Public Property ButtonColor As Color
        Public Property LineColor As Color
    End Class

    Public Class Legend
        Public Property Name As String
    End Class

    Public Class Title
        Public Property Text As String
        Public Property Font As Font
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleCenter
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartArea As String
        Public Property Legend As String
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        ''' <summary>
        ''' XValueType is kept but ignored, unlike the library, which formats X values by it.
        ''' </summary>
        Public Property XValueType As ChartValueType
        Public Property YValueType As ChartValueType
        Public Property Color As Color
        Public Property IsVisibleInLegend As Boolean = True
        Public Property BorderWidth As Integer = 1
        ''' <summary>
        ''' IsValueShownAsLabel is kept, but no value labels are ever drawn in this stub, unlike the
        ''' library.
        ''' </summary>
        Public Property IsValueShownAsLabel As Boolean
        Public ReadOnly Property Points As New DataPointCollection

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class DataPoint
        Public Property Color As Color
        ''' <summary>The X value: a date as its OLE automation number, 0 for a text category.</summary>
        Public Property XValue As Double
        Public Property YValues As Double() = {0}
        Public Property AxisLabel As String = ""
        Public Property IsEmpty As Boolean
    End Class

    Public Class TextAnnotation
        Public Property Name As String
        Public Property Text As String
        Public Property Font As Font
        Public Property AxisX As Axis
        Public Property AxisY As Axis
        Public Property AnchorAlignment As ContentAlignment
        Public Property Alignment As ContentAlignment
        ''' <summary>The category the text stands beside, counted from 1.</summary>
        Public Property AnchorY As Double
        ''' <summary>Where the text starts, in value-axis units.</summary>
        Public Property X As Double
    End Class

End Namespace
