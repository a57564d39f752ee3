' Stand-in for the Chart control of System.Windows.Forms.DataVisualization.Charting (the .NET
' Framework's System.Windows.Forms.DataVisualization assembly), whose Mono build is a shell that
' throws NotImplementedException. It has only what FrmLibre uses: the series of the chart are drawn
' as lines over the axes of its first ChartArea, from the X axis minimum on.

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control

        Public ReadOnly Property ChartAreas As New List(Of ChartArea)
        Public ReadOnly Property Series As SeriesCollection

        Public Sub New()
            Series = New SeriesCollection(Me)
            BackColor = Color.White
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If ChartAreas.Count = 0 Then Exit Sub
            Dim Area As ChartArea = ChartAreas(0)
            Dim G As Graphics = e.Graphics
            ' Room on the left and below for the tick labels.
            Dim Zona As New Rectangle(50, 10, Width - 65, Height - 35)
            If Zona.Width < 10 Or Zona.Height < 10 Then Exit Sub

            ' X runs from the axis minimum (or the first point) to the last point, Y over the
            ' values seen from that minimum on, from 0 when they are all above it.
            Dim XMin As Double = Area.AxisX.Minimum
            If Double.IsNaN(XMin) Then
                XMin = 0
                For Each S In Series
                    If S.Points.X.Count > 0 Then XMin = Math.Min(XMin, S.Points.X.Min)
                Next
            End If
            Dim XMax As Double = XMin, YMin As Double = 0, YMax As Double = 0
            For Each S In Series
                For K = 0 To S.Points.X.Count - 1
                    If S.Points.X(K) >= XMin Then
                        XMax = Math.Max(XMax, S.Points.X(K))
                        YMin = Math.Min(YMin, S.Points.Y(K))
                        YMax = Math.Max(YMax, S.Points.Y(K))
                    End If
                Next
            Next
            Dim PasoX As Double = Paso(Area.AxisX, XMax - XMin)
            XMax = XMin + Math.Max(1, Math.Ceiling((XMax - XMin) / PasoX)) * PasoX
            If Not Double.IsNaN(Area.AxisY.Minimum) Then YMin = Area.AxisY.Minimum
            Dim PasoY As Double = Paso(Area.AxisY, YMax - YMin)
            YMin = Math.Floor(YMin / PasoY) * PasoY
            YMax = YMin + Math.Max(1, Math.Ceiling((YMax - YMin) / PasoY)) * PasoY

            Dim PX = Function(V As Double) CSng(Zona.Left + (V - XMin) / (XMax - XMin) * Zona.Width)
            Dim PY = Function(V As Double) CSng(Zona.Bottom - (V - YMin) / (YMax - YMin) * Zona.Height)

            ' Grid lines and tick labels.
            Using LapizX As New Pen(Area.AxisX.MajorGrid.LineColor), LapizY As New Pen(Area.AxisY.MajorGrid.LineColor),
                  Pincel As New SolidBrush(ForeColor)
                LapizX.DashStyle = Trazo(Area.AxisX.MajorGrid.LineDashStyle)
                LapizY.DashStyle = Trazo(Area.AxisY.MajorGrid.LineDashStyle)
                For V As Double = XMin To XMax + PasoX / 1000 Step PasoX
                    G.DrawLine(LapizX, PX(V), Zona.Top, PX(V), Zona.Bottom)
                    Dim Texto As String = V.ToString("0.##")
                    G.DrawString(Texto, Font, Pincel, PX(V) - G.MeasureString(Texto, Font).Width / 2, Zona.Bottom + 4)
                Next
                For V As Double = YMin To YMax + PasoY / 1000 Step PasoY
                    G.DrawLine(LapizY, Zona.Left, PY(V), Zona.Right, PY(V))
                    Dim Texto As String = V.ToString("0.##")
                    Dim Medida As SizeF = G.MeasureString(Texto, Font)
                    G.DrawString(Texto, Font, Pincel, Zona.Left - Medida.Width - 4, PY(V) - Medida.Height / 2)
                Next
            End Using
            G.DrawLine(Pens.Black, Zona.Left, Zona.Top, Zona.Left, Zona.Bottom)
            G.DrawLine(Pens.Black, Zona.Left, Zona.Bottom, Zona.Right, Zona.Bottom)

            ' Each series as one line, in the order added, so the later ones are on top.
            For Each S In Series
                Dim Puntos As New List(Of PointF)
                For K = 0 To S.Points.X.Count - 1
                    If S.Points.X(K) >= XMin Then Puntos.Add(New PointF(PX(S.Points.X(K)), PY(S.Points.Y(K))))
                Next
                If Puntos.Count < 2 Then Continue For
                Using Lapiz As New Pen(S.Color, S.BorderWidth)
                    Lapiz.DashStyle = Trazo(S.BorderDashStyle)
                    G.DrawLines(Lapiz, Puntos.ToArray)
                End Using
            Next
        End Sub

        ' The axis' Interval, or 1, 2 or 5 times a power of ten; widened so that no more than
        ' about ten lines and labels cross the range.
        Private Shared Function Paso(Eje As Axis, Rango As Double) As Double
            If Rango <= 0 Then Rango = 1
            Dim P As Double = Eje.Interval
            If P <= 0 Then
                Dim Magnitud As Double = 10 ^ Math.Floor(Math.Log10(Rango / 5))
                For Each F In {1, 2, 5, 10}
                    P = F * Magnitud
                    If Rango / P <= 8 Then Exit For
                Next
            End If
            If Rango / P > 10 Then P *= Math.Ceiling(Rango / P / 10)
            Return P
        End Function

        Private Shared Function Trazo(Estilo As ChartDashStyle) As Drawing2D.DashStyle
            Select Case Estilo
                Case ChartDashStyle.Dash : Return Drawing2D.DashStyle.Dash
                Case ChartDashStyle.Dot : Return Drawing2D.DashStyle.Dot
                Case Else : Return Drawing2D.DashStyle.Solid
            End Select
        End Function

    End Class

End Namespace
