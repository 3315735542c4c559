' Stand-in for the chart library (System.Windows.Forms.DataVisualization): the collections of a
' chart, with the calls the program makes on them. Written from those calls only; see README.md.
Imports System.Collections.ObjectModel

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    ''' <summary>A collection that has its chart drawn again whenever an item comes or goes.</summary>
    Public Class ChartElementCollection(Of T)
        Inherits Collection(Of T)
        Protected ReadOnly Chart As Chart

        Friend Sub New(chart As Chart)
            Me.Chart = chart
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            Chart.Invalidate()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As T)
            MyBase.SetItem(index, item)
            Chart.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            Chart.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Chart.Invalidate()
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits ChartElementCollection(Of Series)

        Friend Sub New(chart As Chart)
            MyBase.New(chart)
        End Sub

        Public Overloads Function Add(name As String) As Series
            Dim newSeries As New Series(name)
            Add(newSeries)
            Return newSeries
        End Function

        ''' <summary>The series that goes by this name now, after any renaming.</summary>
        Default Public Overloads ReadOnly Property Item(name As String) As Series
            Get
                For Each s As Series In Me
                    If s.Name = name Then Return s
                Next
                Throw New ArgumentException("No series is named " & name & ".")
            End Get
        End Property
    End Class

    Public Class ChartAreaCollection
        Inherits ChartElementCollection(Of ChartArea)

        Friend Sub New(chart As Chart)
            MyBase.New(chart)
        End Sub

        Public Overloads Function Add(name As String) As ChartArea
            Dim area As New ChartArea(name)
            Add(area)
            Return area
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As ChartArea)
            item.Chart = Chart
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class TitleCollection
        Inherits ChartElementCollection(Of Title)

        Friend Sub New(chart As Chart)
            MyBase.New(chart)
        End Sub

        Public Overloads Function Add(text As String) As Title
            Dim newTitle As New Title With {.Text = text}
            Add(newTitle)
            Return newTitle
        End Function
    End Class

    Public Class AnnotationCollection
        Inherits ChartElementCollection(Of TextAnnotation)

        Friend Sub New(chart As Chart)
            MyBase.New(chart)
        End Sub

        ''' <summary>True when no annotation of this name is on the chart.</summary>
        Public Function IsUniqueName(name As String) As Boolean
            For Each a As TextAnnotation In Me
                If a.Name = name Then Return False
            Next
            Return True
        End Function
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        ''' <summary>
        ''' Adds a point. x is a text category, a date or a number; y is a number, text holding a
        ''' number, or DBNull for an empty point of value 0.
        ''' </summary>
        Public Function AddXY(x As Object, y As Object) As Integer
            Dim point As New DataPoint
            If TypeOf x Is String Then
                point.AxisLabel = x
            ElseIf TypeOf x Is DateTime Then
                point.XValue = CDate(x).ToOADate()
            Else
                point.XValue = CDbl(x)
            End If
            If y Is Nothing OrElse IsDBNull(y) Then
                point.IsEmpty = True
            Else
                point.YValues(0) = CDbl(y)
            End If
            Add(point)
            Return Count - 1
        End Function
    End Class

End Namespace
