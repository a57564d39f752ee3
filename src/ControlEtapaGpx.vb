' Loads a GPX track from XML, smooths its elevations and projects each point to metres. It keeps
' only points more than 5 m from the last kept one, storing the cumulative distance in "inc". The
' constructor then derives slope percentages and precomputes two polylines: an elevation profile
' for pnl and a plan view for pnlC. Paint and PaintCircuito draw these with a red marker at the
' first kept point whose distance reaches PosActual, and GetPendiente returns the smoothed slope
' there. Everything relies on TbDatos and the bounds filled by the constructor.
Imports System.Math

Public Class ControlEtapaGpx
    Public Function GetTotalDist() As Double
        ' The last kept row carries the running total, in metres, of the distances between kept
        ' points.
        Return TbDatos.Rows(TbDatos.Rows.Count - 1)("inc")
    End Function
    Public Function GetMaxDesnivel() As Double
        Return DifAltura
    End Function
    Private mPosActual As Double = 0
    Public Property PosActual As Double
        Get
            Return mPosActual
        End Get
        Set(value As Double)
            mPosActual = value
        End Set
    End Property
    ''' <summary>
    ''' Scans from row 1, since the seed row has no slope, and returns the smoothed slope of the
    ''' first row whose distance reaches PosActual; returns 0 once PosActual is past the end.
    ''' </summary>
    Public Function GetPendiente() As Double
        For n = 1 To TbDatos.Rows.Count - 1
            Dim dr As DataRow = TbDatos.Rows(n)
            If dr("inc") >= mPosActual Then
                Return dr("pendF")
            End If
        Next
        Return 0
    End Function
    ''' <summary>
    ''' Origin of the profile chart in panel pixels; TTransY counts upward from TIniY.
    ''' </summary>
    Private TIniX As Integer
    Private TIniY As Integer
    Private TAltura As Integer
    Private TAnchura As Integer
    Private TMax As Double
    Private pnl As Panel
    Private pnlC As Panel
    Private TbDatos As DataTable
    Private AlturaMinima As Double
    Private AlturaMaxima As Double
    Private DifAltura As Double
    Private XMin As Double
    Private XMax As Double
    Private YMin As Double
    Private YMax As Double
    Private TIniXC As Integer
    Private TIniYC As Integer

    Private penRelieve As New Pen(Color.Blue, 2)
    Private PolyRelieve As New List(Of PointF)


    Private XCMin As Double
    Private XCMax As Double
    Private YCMin As Double
    Private YCMax As Double
    Private MaxPend As Double = 20
    Private penCircuito As New Pen(Color.Blue, 2)
    Private PolyCircuito As New List(Of PointF)
    Private penPendiente As New Pen(Color.Blue, 2)
    Private PolyPendiente As New List(Of PointF)
    Private penPendienteF As New Pen(Color.LightBlue, 2)
    Private PolyPendienteF As New List(Of PointF)
    Private penDatos As New Pen(Color.Black, 1)
    Public Sub New(pnl As Panel, pnlC As Panel, stfile As String)
        Me.pnl = pnl
        Me.pnlC = pnlC
        ' DoubleBuffered is protected on Panel, so it is set through reflection to reduce flicker
        ' when repainting.
        pnl.GetType.GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(pnl, True, Nothing)
        pnlC.GetType.GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(pnlC, True, Nothing)

        ' Margins are 50 px left, 40 px bottom and top, and 10 px right, so a 400x300 panel gives
        ' origin (50, 260), height 220 and width 340.
        TIniX = 50
        TIniY = pnl.Height - 40
        TAltura = pnl.Height - 40 - 40
        TAnchura = pnl.Width - TIniX - 10

        TIniXC = 5
        TIniYC = pnlC.Height - 10


        Dim ds As New DataSet
        Dim filtroEle As New Filtro(50)
        ds.ReadXml(stfile)
        Dim dt As DataTable = ds.Tables("trkpt")
        dt.Columns.Add("Num", GetType(Integer))
        dt.Columns.Add("X", GetType(Double))
        dt.Columns.Add("Y", GetType(Double))
        dt.Columns.Add("inc", GetType(Double))
        dt.Columns.Add("ele2", GetType(Double))
        dt.Columns.Add("pend", GetType(Double))
        dt.Columns.Add("pendF", GetType(Double))

        ' Clone copies only the schema, including the columns just added, so TbDatos starts empty.
        TbDatos = dt.Clone

        For n = 1 To 100
            filtroEle.acumular(Val(dt.Rows(0)("ele")))
        Next
        ' Pins the filter to the first elevation so the smoothed series starts there rather than
        ' climbing from 0.
        filtroEle.SetValue(Val(dt.Rows(0)("ele")))
        Dim gradostorad = PI / 180
        AlturaMinima = Val(dt.Rows(0)("ele"))
        AlturaMaxima = Val(dt.Rows(0)("ele"))
        ' Uses x = R·cos(lat)·cos(lon) and y = R·cos(lat)·sin(lon) with R = 6371000 m; the bounds
        ' start at the first point.
        XMin = 6371000 * Cos(Val(dt.Rows(0)("lat")) * gradostorad) * Cos(Val(dt.Rows(0)("lon")) * gradostorad)
        XMax = XMin
        YMin = 6371000 * Cos(Val(dt.Rows(0)("lat")) * gradostorad) * Sin(Val(dt.Rows(0)("lon")) * gradostorad)
        YMax = YMin

        ' Seed row for the first point; its x and y are still empty here and are copied in when
        ' the loop handles n = 0.
        Dim dr As DataRow = TbDatos.NewRow
        dr("num") = 0
        dr("lat") = Val(dt.Rows(0)("lat"))
        dr("lon") = Val(dt.Rows(0)("lon"))
        dr("ele") = Val(dt.Rows(0)("ele"))
        dr("ele2") = Val(dt.Rows(0)("ele"))
        dr("x") = dt.Rows(0)("x")
        dr("y") = dt.Rows(0)("y")
        dr("inc") = 0
        TbDatos.Rows.Add(dr)

        ' Counts the kept rows, so TbDatos.Rows(n2 - 1) is always the last kept point.
        Dim n2 As Integer = 1
        For n = 0 To dt.Rows.Count - 1
            dt.Rows(n)("Num") = n
            dt.Rows(n)("ele2") = filtroEle.acumular(Val(dt.Rows(n)("ele")))
            Dim lat = Val(dt.Rows(n)("lat"))
            Dim [long] = Val(dt.Rows(n)("lon"))

            Dim x = 6371000 * Cos(lat * gradostorad) * Cos([long] * gradostorad)
            dt.Rows(n)("x") = x
            Dim y = 6371000 * Cos(lat * gradostorad) * Sin([long] * gradostorad)
            dt.Rows(n)("y") = y

            If dt.Rows(n)("ele2") > AlturaMaxima Then AlturaMaxima = dt.Rows(n)("ele2")
            If dt.Rows(n)("ele2") < AlturaMinima Then AlturaMinima = dt.Rows(n)("ele2")
            If x > XMax Then XMax = x
            If x < XMin Then XMin = x
            If y > YMax Then YMax = y
            If y < YMin Then YMin = y
            If n = 0 Then
                dt.Rows(n)("inc") = 0
                TbDatos.Rows(n)("x") = dt.Rows(n)("x")
                TbDatos.Rows(n)("y") = dt.Rows(n)("y")
            Else
                ' Distance is measured from the last kept point, not the previous raw one, so
                ' short steps add up: with points 2 m apart, every third one (6 m) is kept.
                Dim difx As Double = dt.Rows(n)("x") - TbDatos.Rows(n2 - 1)("x")
                Dim dify As Double = dt.Rows(n)("y") - TbDatos.Rows(n2 - 1)("y")
                dt.Rows(n)("inc") = Math.Sqrt(difx ^ 2 + dify ^ 2)
            End If
            Dim dif As Double = dt.Rows(n)("inc")
            If dif > 5 Then

                Dim dr2 As DataRow = TbDatos.NewRow
                dr2("num") = n2 + 1
                dr2("lat") = dt.Rows(n)("lat")
                dr2("lon") = dt.Rows(n)("lon")
                dr2("ele") = dt.Rows(n)("ele")
                dr2("ele2") = dt.Rows(n)("ele2")
                dr2("x") = dt.Rows(n)("x")
                dr2("y") = dt.Rows(n)("y")
                dr2("inc") = TbDatos.Rows(n2 - 1)("inc") + dif

                TbDatos.Rows.Add(dr2)
                n2 += 1
            End If
        Next

        DifAltura = AlturaMaxima - AlturaMinima
        TMax = TbDatos.Rows(TbDatos.Rows.Count - 1)("inc")
        Dim filtro2 As New Filtro(5)

        For n = 1 To TbDatos.Rows.Count - 1
            ' Slope in percent: a 3 m rise over 50 m gives 6. A zero run, or a result beyond ±100,
            ' gives 0.
            Dim dif2 As Double = TbDatos.Rows(n)("inc") - TbDatos.Rows(n - 1)("inc")
            Dim dife As Double = TbDatos.Rows(n)("ele2") - TbDatos.Rows(n - 1)("ele2")
            Dim pend As Double = 0
            If dif2 = 0 Then
            Else
                pend = dife * 100 / dif2
                If pend > 100 Then pend = 0
                If pend < -100 Then pend = 0
                TbDatos.Rows(n)("pend") = pend
            End If
            TbDatos.Rows(n)("pend") = pend
            ' Filtro(5) smooths slopes faster than the elevation filter does; GetPendiente reads
            ' this smoothed value.
            TbDatos.Rows(n)("pendF") = filtro2.acumular(pend)

            Dim d As Double = TbDatos.Rows(n)("inc")
            ' Distance is scaled to the chart width: with TAnchura 340 and TMax 17000 m, 8500 m
            ' maps to x = 50 + 170 = 220. A flat track sits on the baseline.
            Dim dt2 As Integer = TTransX(CInt(d * TAnchura / TMax))
            Dim pt As New PointF
            pt.X = dt2
            If DifAltura <> 0 Then
                pt.Y = TTransY(CInt((TbDatos.Rows(n)("ele2") - AlturaMinima) * TAltura / DifAltura))
            Else
                pt.Y = TTransY(0)
            End If
            ' Profile points start at row 1, so the seed point is not plotted.
            PolyRelieve.Add(pt)

            pt = New PointF
            ' Each axis is stretched over its own range to a square of side pnlC.Height - 20 with
            ' a 10 px margin; y is flipped so that larger y appears higher.
            pt.X = 10 + (TbDatos.Rows(n)("x") - XMin) * (pnlC.Height - 20) / (XMax - XMin)
            pt.Y = pnlC.Height - (10 + (TbDatos.Rows(n)("y") - YMin) * (pnlC.Height - 20) / (YMax - YMin))
            PolyCircuito.Add(pt)
        Next

    End Sub
    ''' <summary>
    ''' Converts chart coordinates to panel pixels, with x running right from TIniX and y running up
    ''' from TIniY.
    ''' </summary>
    Private Function TTransX(x As Integer) As Integer
        Return TIniX + x
    End Function
    Private Function TTransY(y As Integer) As Integer
        Return TIniY - y
    End Function
    Private Sub TLinea(G As Graphics, p As Pen, Xi As Integer, Yi As Integer, Xf As Integer, Yf As Integer)
        G.DrawLine(p, TIniX + Xi, TIniY - Yi, TIniX + Xf, TIniY - Yf)
    End Sub
    Public Sub Paint(G As Graphics)
        ' Nothing is drawn while General.Placa.Iniciada is False.
        If Not General.Placa.Iniciada Then
            Exit Sub
        End If
        Dim fuente = New Font("Arial", 10)
        Dim pincel = System.Drawing.Brushes.Black
        G.DrawLine(penDatos, TIniX, TIniY, TIniX + TAnchura, TIniY)
        G.DrawLine(penDatos, TIniX, TIniY, TIniX, TIniY - TAltura)
        Dim dist As Double = 0
        Dim disti As Double = GetTotalDist()
        ' A tick is drawn every 1 km and every onkm-th tick gets a label, so a 35 km track is
        ' labelled at 0, 5, …, 35 km.
        Dim onkm As Integer = 1
        If disti > 10000 Then onkm = 2
        If disti > 20000 Then onkm = 5
        If disti > 50000 Then onkm = 10
        If disti > 100000 Then onkm = 20
        Dim n2 As Integer = 0
        While dist <= disti
            Dim x2 As Integer = TTransX(CInt(dist * TAnchura / TMax))
            G.DrawLine(penDatos, x2, TIniY, x2, TIniY + 3)
            If (n2 Mod onkm) = 0 Then
                G.DrawLine(penDatos, x2, TIniY, x2, TIniY + 15)
                G.DrawString(CInt(dist / 1000) & " Km", fuente, pincel, x2 + 1, TIniY + 6)
            End If
            n2 += 1
            dist += 1000
        End While

        Dim minA As Double = 0
        Dim maxA As Double = AlturaMaxima - AlturaMinima
        ' Labels are heights above AlturaMinima; a 300 m range uses 50 m steps, giving labels from
        ' 0 to 250 m because the loop stops before the range.
        Dim onm As Integer = 10
        If maxA > 50 Then onm = 20
        If maxA > 100 Then onm = 50
        If maxA > 500 Then onm = 100
        If maxA > 1000 Then onm = 200
        n2 = 0
        While minA < maxA
            Dim y2 As Integer = TTransY(CInt(minA * TAltura / DifAltura))
            G.DrawLine(penDatos, TIniX, y2, TIniX - 3, y2)
            G.DrawString(CInt(minA) & " m", fuente, pincel, TIniX - 50, y2 - 12)
            minA += onm
        End While

        fuente.Dispose()
        G.DrawLines(penRelieve, PolyRelieve.ToArray)

        ' The marker goes on the first kept row whose distance reaches PosActual; none is drawn
        ' past the end.
        For n = 0 To TbDatos.Rows.Count - 1
            Dim dr As DataRow = TbDatos.Rows(n)
            If dr("inc") >= mPosActual Then
                Dim p As New Pen(Color.Red, 3)
                Dim d As Double = dr("inc")
                Dim dt As Integer = TTransX(CInt(d * TAnchura / TMax))
                Dim pt As New PointF
                pt.X = dt
                If DifAltura <> 0 Then
                    pt.Y = TTransY(CInt((dr("ele2") - AlturaMinima) * TAltura / DifAltura))
                Else
                    pt.Y = TTransY(0)
                End If
                G.DrawEllipse(p, pt.X - 4, pt.Y - 4, 8, 8)
                p.Dispose()
                Exit For
            End If
        Next


    End Sub
    Public Sub PaintCircuito(G As Graphics)
        If Not General.Placa.Iniciada Then
            Exit Sub
        End If

        G.DrawLines(penCircuito, PolyCircuito.ToArray)
        For n = 0 To TbDatos.Rows.Count - 1
            Dim dr As DataRow = TbDatos.Rows(n)
            If dr("inc") >= mPosActual Then
                Dim p As New Pen(Color.Red, 3)
                Dim pt As New PointF
                ' Uses the same scaling as the plan polyline built in the constructor.
                pt.X = 10 + (dr("x") - XMin) * (pnlC.Height - 20) / (XMax - XMin)
                pt.Y = pnlC.Height - (10 + (dr("y") - YMin) * (pnlC.Height - 20) / (YMax - YMin))

                G.DrawEllipse(p, pt.X - 4, pt.Y - 4, 8, 8)
                p.Dispose()
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' First-order smoother: each value moves the state 1/division of the way toward it, so with
    ''' division 5 and a start of 0, inputs of 10 give 2, then 3.6.
    ''' </summary>
    Public Class Filtro
        Public valor As Double = 0
        Dim division As Double = 50
        Public Sub New(division As Double)
            Me.division = division
        End Sub
        Public Function acumular(v As Double)
            Dim dif As Double = valor - v
            valor -= dif / division
            Return valor
        End Function
        Public Sub SetValue(v As Double)
            valor = v
        End Sub
    End Class
End Class
