' Stand-in for the chart areas, axes and series of System.Windows.Forms.DataVisualization.Charting
' (the .NET Framework's System.Windows.Forms.DataVisualization assembly), whose Mono build is a
' shell that throws NotImplementedException. Only the members that FrmLibre uses.

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum ChartDashStyle
        Dash = 1
        Dot = 4
        Solid = 5
    End Enum

    ' Every series is drawn as a plain line.
    Public Enum SeriesChartType
        FastLine = 6
    End Enum

    Public Class ChartArea
        Public Property Name As String
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Axis
        ' NaN until set: the axis then starts at its lowest value.
        Public Property Minimum As Double = Double.NaN
        ' 0 until set: the chart then picks the step.
        Public Property Interval As Double
        Public ReadOnly Property MajorGrid As New Grid
    End Class

    Public Class Grid
        Public Property LineColor As Color = Color.Black
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
    End Class

    Public Class SeriesCollection
        Inherits Collections.ObjectModel.Collection(Of Series)

        Private ReadOnly Grafica As Chart

        Friend Sub New(Grafica As Chart)
            Me.Grafica = Grafica
        End Sub

        Public Overloads Function Add(name As String) As Series
            Dim S As New Series(Grafica)
            S.Name = name
            Add(S)
            Return S
        End Function

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Grafica.Invalidate()
        End Sub
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartType As SeriesChartType
        Public Property Color As Color
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property Font As Font
        Public ReadOnly Property Points As DataPointCollection

        Friend Sub New(Grafica As Chart)
            Points = New DataPointCollection(Grafica)
        End Sub
    End Class

    Public Class DataPointCollection
        Private ReadOnly Grafica As Chart
        Friend ReadOnly X As New List(Of Double)
        Friend ReadOnly Y As New List(Of Double)

        Friend Sub New(Grafica As Chart)
            Me.Grafica = Grafica
        End Sub

        ' One point for each row of the DataView: xField gives its X and yFields, one field, its Y.
        ' A row whose value is still empty (a workout's table is built ahead) gives no point.
        Public Sub DataBind(dataSource As IEnumerable, xField As String, yFields As String, otherFields As String)
            X.Clear()
            Y.Clear()
            For Each Fila As DataRowView In dataSource
                If Fila(xField) Is DBNull.Value Or Fila(yFields) Is DBNull.Value Then Continue For
                X.Add(Convert.ToDouble(Fila(xField)))
                Y.Add(Convert.ToDouble(Fila(yFields)))
            Next
            Grafica.Invalidate()
        End Sub
    End Class

End Namespace
