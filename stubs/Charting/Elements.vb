' Stand-in for the chart elements of System.Windows.Forms.DataVisualization.Charting (chart areas and
' their axes, legends, series and their data points, the name-indexed collections and the enums),
' which Mono ships unimplemented. Only the members that the program's chart forms use are here, and
' a point's XValue and YValues, which the tests read.
' Chart.vb draws them.

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point
        Line
    End Enum

    Public Enum ChartDashStyle
        Solid
        Dash
        DashDot
    End Enum

    Public Enum MarkerStyle
        None
        Diamond
    End Enum

    ''' <summary>An element found by name in its chart's collection.</summary>
    Public MustInherit Class ChartNamedElement
        Public Property Name As String = ""
        Friend Owner As Chart
    End Class

    ''' <summary>A chart's areas, legends or series: indexed by position or by name, names unique.</summary>
    Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits Collection(Of T)

        Friend ReadOnly Owner As Chart

        Friend Sub New(owner As Chart)
            Me.Owner = owner
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                For Each element In Me
                    If element.Name = name Then Return element
                Next
                Throw New ArgumentException("No chart element is named '" & name & "'.", "name")
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            If Me.Any(Function(element) element.Name = item.Name) Then
                Throw New ArgumentException("A chart element named '" & item.Name & "' already exists.")
            End If
            item.Owner = Owner
            MyBase.InsertItem(index, item)
            Owner.Changed()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As T)
            RemoveItem(index)
            InsertItem(index, item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me.Item(index).Owner = Nothing
            MyBase.RemoveItem(index)
            Owner.Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each element In Me
                element.Owner = Nothing
            Next
            MyBase.ClearItems()
            Owner.Changed()
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits ChartNamedElementCollection(Of Series)

        Friend Sub New(owner As Chart)
            MyBase.New(owner)
        End Sub

        ''' <summary>Adds an empty series of that name; throws ArgumentException when the name is taken.</summary>
        Public Overloads Function Add(name As String) As Series
            Dim added As New Series() With {.Name = name}
            Add(added)
            Return added
        End Function
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement
        Public ReadOnly Property AxisX As New Axis()
        Public ReadOnly Property AxisY As New Axis()
    End Class

    Public Class Legend
        Inherits ChartNamedElement
    End Class

    Public Class LabelStyle
        Public Property Format As String = ""
        Public Property Enabled As Boolean = True
    End Class

    ''' <summary>
    ''' One axis of a chart area. Minimum, Maximum and Interval left NaN (or Interval 0) are fitted to
    ''' the data when drawn. Crossing is the value on this axis where the other axis is drawn (NaN: at
    ''' this axis' minimum); IsMarksNextToAxis False keeps ticks and labels at the plot's edge.
    ''' </summary>
    Public Class Axis
        Public Property Title As String = ""
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property Interval As Double = Double.NaN
        Public Property Crossing As Double = Double.NaN
        Public Property IsMarksNextToAxis As Boolean = True
        Public ReadOnly Property LabelStyle As New LabelStyle()

        ' The scale of the last drawing: low end, high end and step between ticks.
        Friend Low, High, StepSize As Double

        Friend Sub Fit(dataMin As Double, dataMax As Double)
            If Not dataMin <= dataMax Then dataMin = 0 : dataMax = 1
            Low = If(Double.IsNaN(Minimum), dataMin, Minimum)
            High = If(Double.IsNaN(Maximum), dataMax, Maximum)
            If Double.IsInfinity(Low) OrElse Double.IsInfinity(High) Then Low = 0 : High = 1
            If Not High > Low Then
                If Double.IsNaN(Minimum) AndAlso Not Double.IsNaN(Maximum) Then Low = High - 1 Else High = Low + 1
            End If
            If Interval > 0 AndAlso (High - Low) / Interval <= 100 Then
                StepSize = Interval
            Else
                ' Auto: a 1, 2 or 5 times a power of ten giving about five divisions.
                Dim raw = (High - Low) / 5
                Dim power = Math.Pow(10, Math.Floor(Math.Log10(raw)))
                Dim f = raw / power
                StepSize = power * If(f <= 1, 1, If(f <= 2, 2, If(f <= 5, 5, 10)))
            End If
            If Double.IsNaN(Minimum) Then Low = Math.Floor(Low / StepSize + 0.000000001) * StepSize
            If Double.IsNaN(Maximum) Then High = Math.Ceiling(High / StepSize - 0.000000001) * StepSize
        End Sub

        Friend Function Ticks() As List(Of Double)
            Dim values As New List(Of Double)
            For i = 0 To CInt(Math.Floor((High - Low) / StepSize + 0.000000001))
                Dim v = Low + i * StepSize
                If Math.Abs(v) < StepSize * 0.000000001 Then v = 0
                values.Add(v)
            Next
            Return values
        End Function

        ''' <summary>Formats a tick value: "{0.00}" and "{0:0.00}" both mean the number format "0.00".</summary>
        Friend Function FormatLabel(value As Double) As String
            Dim f = If(LabelStyle.Format, "")
            If f.StartsWith("{") AndAlso f.EndsWith("}") Then
                f = f.Substring(1, f.Length - 2)
                If f.Contains(":") Then f = f.Substring(f.IndexOf(":") + 1)
            End If
            Return value.ToString(f)
        End Function
    End Class

    Public Class Series
        Inherits ChartNamedElement
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        ''' <summary>Color.Empty takes the chart's palette colour for the series' position.</summary>
        Public Property Color As Color = Color.Empty
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        ''' <summary>Shown over a point; #VALX{format} and #VALY{format} become its values.</summary>
        Public Property ToolTip As String = ""
        Public ReadOnly Property Points As DataPointCollection

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double() = {0}

        Friend ReadOnly Property YValue As Double
            Get
                Return YValues(0)
            End Get
        End Property
        Public Property MarkerStyle As MarkerStyle = MarkerStyle.None
        Public Property MarkerSize As Integer = 5
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Private ReadOnly series As Series

        Friend Sub New(series As Series)
            Me.series = series
        End Sub

        Public Sub AddXY(xValue As Double, yValue As Double)
            Add(New DataPoint() With {.XValue = xValue, .YValues = {yValue}})
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As DataPoint)
            MyBase.InsertItem(index, item)
            If series.Owner IsNot Nothing Then series.Owner.Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            If series.Owner IsNot Nothing Then series.Owner.Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If series.Owner IsNot Nothing Then series.Owner.Changed()
        End Sub
    End Class

End Namespace
