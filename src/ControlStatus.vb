' Draws a moving-window chart of a DataTable's rows into a Graphics, sized to fit a panel. The
' constructor only stores the panel and table and turns on double buffering; all the work happens
' in Paint. Paint copies the last MaxT units of Num into a cloned table rebased to zero, picks
' full scales for power and torque from the peaks, and then draws axes, scale columns, grid lines
' and six polylines. Paint sets the origin and size fields that TransX, TransY and Linea read, so
' those helpers give meaningful results only once Paint has set them. The table is read by the
' column names Num, wat, watRef, torque, torqueRef, ppm and rpm.
Imports System.Drawing.Drawing2D

Public Class ControlStatus
    ''' <summary>
    ''' Plot origin in panel pixels and the plot size, recomputed from the panel size on every
    ''' Paint.
    ''' </summary>
    Private IniX As Integer
    Private IniY As Integer
    Private Altura As Integer
    Private Anchura As Integer
    ''' <summary>
    ''' MaxTiempo is the x span in Num units. MaxPwr and MaxTorke are the full-scale values for
    ''' power and torque; ppm and rpm instead use a fixed scale of 200.
    ''' </summary>
    Private MaxTiempo As Integer
    Private MaxPwr As Integer
    Private MaxTorke As Integer

    Private pnl As Panel
    Private TbDatos As DataTable

    Public Sub New(pnl As Panel, TbDatos As DataTable)
        Me.pnl = pnl
        Me.TbDatos = TbDatos

        ' Control.DoubleBuffered is protected, so it is reached through reflection with NonPublic
        ' binding; drawing into an off-screen buffer keeps repeated repaints from flickering.
        Dim aProp = pnl.[GetType]().GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)

        aProp.SetValue(pnl, True, Nothing)
    End Sub

    ''' <summary>
    ''' Adds the left margin, turning a chart x into a panel x.
    ''' </summary>
    Private Function TransX(x As Integer) As Integer
        Return IniX + x
    End Function
    ''' <summary>
    ''' Flips the axis so that chart y = 0 falls on the baseline IniY and larger values move up the
    ''' screen.
    ''' </summary>
    Private Function TransY(y As Integer) As Integer
        Return IniY - y
    End Function

    ''' <summary>
    ''' Draws a segment given in chart coordinates, applying the same shift and flip as TransX and
    ''' TransY.
    ''' </summary>
    Private Sub Linea(G As Graphics, p As Pen, Xi As Integer, Yi As Integer, Xf As Integer, Yf As Integer)
        G.DrawLine(p, IniX + Xi, IniY - Yi, IniX + Xf, IniY - Yf)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole chart on each call; MaxT is the visible window in Num units. Nothing is
    ''' drawn until General.Placa.Iniciada is true.
    ''' </summary>
    Public Sub Paint(G As Graphics, Optional MaxT As Integer = 300)
        If Not General.Placa.Iniciada Then Return
        ' At least two rows are needed because the window search below starts at row index 1.
        If TbDatos.Rows.Count < 2 Then Return
        ' Any exception, such as a DBNull in Num or a missing column, is swallowed, leaving the
        ' frame as drawn up to that point.
        Try
            ' Clone copies the column schema but no rows, so the visible slice is built without
            ' changing the source table.
            Dim Tbaux = TbDatos.Clone()
            ' Windows of 60 s or less are copied whole only while the session is still shorter than
            ' the window.
            If MaxT > 60 OrElse TbDatos.Rows(TbDatos.Rows.Count - 1)("Num") > MaxT Then
                ' TMin is the earliest Num kept. With a last Num of 500 and a MaxT of 300, rows
                ' from Num 200 onward are shown.
                Dim TMin = TbDatos.Rows(TbDatos.Rows.Count - 1)("Num") - MaxT
                ' The search starts at row 1, so row 0 is never chosen as the start. If the last
                ' Num is below MaxT, TMin is negative and row 1 is taken at once.
                Dim e1 = 1
                Do While TbDatos.Rows(e1)("Num") < TMin
                    e1 += 1
                Loop
                ' dx is the Num of the first kept row, and subtracting it puts that row at x = 0.
                ' If the first kept row has Num 201, a Num of 500 becomes 299.
                Dim dx As Double = TbDatos.Rows(e1)("Num")

                ' Starting the For at the e1 just found continues from that row to the end of the
                ' table.
                For e1 = e1 To TbDatos.Rows.Count - 1
                    Dim nv = Tbaux.NewRow()
                    For Each c As DataColumn In TbDatos.Columns
                        nv(c.ColumnName) = TbDatos.Rows(e1)(c.ColumnName)
                    Next
                    ' Only Num is shifted; every other column is copied unchanged.
                    nv("Num") -= dx
                    Tbaux.Rows.Add(nv)
                Next
            Else
                ' Short sessions are copied whole with Num unchanged.
                For e1 = 0 To TbDatos.Rows.Count - 1
                    Dim nv = Tbaux.NewRow()
                    For Each c As DataColumn In TbDatos.Columns
                        nv(c.ColumnName) = TbDatos.Rows(e1)(c.ColumnName)
                    Next
                    Tbaux.Rows.Add(nv)
                Next
            End If

            ' A 130-pixel left margin holds the four scale columns. A panel 300 high and 800 wide
            ' gives IniY 270, Altura 250 (so the plot top is at pixel 20) and Anchura 660.
            IniX = 130
            IniY = pnl.Height - 20 - 10
            Altura = pnl.Height - 30 - 10 - 10
            Anchura = pnl.Width - IniX - 10
            MaxTiempo = MaxT

            ' These defaults are kept when the slice has two rows or fewer, because the peak scan
            ' below runs only with more than two.
            MaxPwr = 200
            MaxTorke = 200
            If Tbaux.Rows.Count > 2 Then
                ' Peaks cover both the measured and the reference values, so a reference line
                ' above the measured one still fits the scale. Null cells are skipped, and
                ' DataTable column lookup ignores case, so "Wat" and "wat" name the same column.
                Dim PwrMAx As Double = 0
                Dim TorMax As Double = 0
                For Each r As DataRow In Tbaux.Rows()
                    If Not IsDBNull(r("Wat")) Then
                        If r("wat") > PwrMAx Then
                            PwrMAx = r("wat")
                        End If
                    End If
                    If Not IsDBNull(r("WatRef")) Then
                        If r("watRef") > PwrMAx Then
                            PwrMAx = r("watRef")
                        End If
                    End If

                    If Not IsDBNull(r("torque")) Then
                        If r("torque") > TorMax Then
                            TorMax = r("torque")
                        End If
                    End If
                    If Not IsDBNull(r("torqueref")) Then
                        If r("torqueref") > TorMax Then
                            TorMax = r("torqueref")
                        End If
                    End If
                Next

                ' Rounds the peak up to the next fixed step; a 350 W peak gives a 400 scale, and past
                ' 1200 the next multiple of 200.
                If PwrMAx <= 100 Then
                    MaxPwr = 100
                ElseIf PwrMAx <= 200 Then
                    MaxPwr = 200
                ElseIf PwrMAx <= 400 Then
                    MaxPwr = 400
                ElseIf PwrMAx <= 800 Then
                    MaxPwr = 800
                ElseIf PwrMAx <= 1000 Then
                    MaxPwr = 1000
                ElseIf PwrMAx <= 1200 Then
                    MaxPwr = 1200
                Else
                    MaxPwr = Math.Ceiling(PwrMAx / 200) * 200
                End If
                ' Torque uses the same steps as power: 90 gives 100, 450 jumps to 800 because
                ' there is no 600 step, and 1250 gives Ceiling(6.25) * 200 = 1400.
                If TorMax <= 100 Then
                    MaxTorke = 100
                ElseIf TorMax <= 200 Then
                    MaxTorke = 200
                ElseIf TorMax <= 400 Then
                    MaxTorke = 400
                ElseIf TorMax <= 800 Then
                    MaxTorke = 800
                ElseIf TorMax <= 1000 Then
                    MaxTorke = 1000
                ElseIf TorMax <= 1200 Then
                    MaxTorke = 1200
                Else
                    MaxTorke = Math.Ceiling(TorMax / 200) * 200
                End If
            End If

            ' The baseline spans the plot width, and the vertical axis stands 5 pixels taller than
            ' Altura.
            Dim p1 As New Pen(Color.White, 2)
            Linea(G, p1, 0, 0, Anchura, 0)
            Linea(G, p1, 0, 0, 0, Altura + 5)

            ' Four grey columns, each 28 pixels wide, hold one scale each. Their footer letters
            ' match the line colours drawn later: red H for ppm, green C for rpm, blue W for power
            ' and orange P for torque.
            G.FillRectangle(Brushes.LightGray, 5, 10, 28, pnl.Height - 10 - 20)
            G.FillRectangle(Brushes.LightGray, 35, 10, 28, pnl.Height - 10 - 20)
            G.FillRectangle(Brushes.LightGray, 65, 10, 28, pnl.Height - 10 - 20)
            G.FillRectangle(Brushes.LightGray, 95, 10, 28, pnl.Height - 10 - 20)
            Dim ftit = New Font("Arial", 10, FontStyle.Bold)
            G.FillRectangle(Brushes.Red, 5, pnl.Height - 40, 28, 20)
            G.DrawString("H", ftit, Brushes.LightGray, 9, pnl.Height - 40 + 2)
            G.FillRectangle(Brushes.Green, 35, pnl.Height - 40, 28, 20)
            G.DrawString("C", ftit, Brushes.LightGray, 39, pnl.Height - 40 + 2)
            G.FillRectangle(Brushes.Blue, 65, pnl.Height - 40, 28, 20)
            G.DrawString("W", ftit, Brushes.LightGray, 69, pnl.Height - 40 + 2)
            G.FillRectangle(Brushes.Orange, 95, pnl.Height - 40, 28, 20)
            G.DrawString("P", ftit, Brushes.LightGray, 99, pnl.Height - 40 + 2)

            Dim p2 As New Pen(Color.LightGray, 1)
            Dim fEscala = New Font("Arial", 10)
            ' Five horizontal grid lines sit at quarters of Altura, and the baseline (e1 = 0) gets
            ' no label. With MaxPwr 400 the W column reads 100 to 400, while H and C always read
            ' 50 to 200 to match their fixed scale of 200.
            For e1 = 0 To 4
                Linea(G, p2, 0, Altura * e1 / 4, Anchura, Altura * e1 / 4)
                If e1 = 0 Then Continue For
                G.DrawString(200 * e1 / 4, fEscala, Brushes.Black, 10, IniY - 10 - Altura * e1 / 4)
                G.DrawString(200 * e1 / 4, fEscala, Brushes.Black, 40, IniY - 10 - Altura * e1 / 4)
                G.DrawString(MaxPwr * e1 / 4, fEscala, Brushes.Black, 70, IniY - 10 - Altura * e1 / 4)
                G.DrawString(MaxTorke * e1 / 4, fEscala, Brushes.Black, 100, IniY - 10 - Altura * e1 / 4)
            Next
            ' Vertical grid lines fall every 60 Num units, or every 1 unit for windows of 60 or
            ' less; MaxT 300 gives lines at 60, 120, 180, 240 and 300.
            Dim ini As Integer = 60
            If MaxT <= 60 Then
                ini = 1
            End If
            For e1 = ini To MaxTiempo Step ini
                ' In chart coordinates the line runs from y = Height - 40 down to y = -10, which
                ' on screen spans from pixel row 10 to Height - 20.
                Linea(G, p2, e1 * Anchura / MaxTiempo, pnl.Height - 40, e1 * Anchura / MaxTiempo, -10)
            Next

            Dim prHr As New Pen(Color.Red, 2)
            Dim prCa As New Pen(Color.Green, 2)
            Dim prPm As New Pen(Color.Blue, 2)
            ' Reference series share the colour of their measured series but use a 3-pixel pen, so
            ' the two are told apart by width.
            Dim prPw As New Pen(Color.Blue, 3)
            Dim prTm As New Pen(Color.Orange, 2)
            Dim prTw As New Pen(Color.Orange, 3)

            Dim pthr As New List(Of PointF)
            Dim ptca As New List(Of PointF)
            Dim ptpm As New List(Of PointF)
            Dim ptpw As New List(Of PointF)
            Dim pttm As New List(Of PointF)
            Dim pttw As New List(Of PointF)

            For e1 = 0 To Tbaux.Rows.Count - 1
                ' Row 0 is forced to x = 0, and the other rows use their Num, which is already
                ' rebased in the windowed case.
                Dim t As Double = 0
                If e1 <> 0 Then
                    t = Tbaux.Rows(e1)("num")
                End If
                ' Maps time to pixels, rounding to a whole pixel through TransX's Integer
                ' parameter; with Anchura 660 and MaxTiempo 300, t = 150 gives x = 130 + 330 =
                ' 460.
                Dim xan As Integer = TransX(t * Anchura / MaxTiempo)
                Dim pt As New PointF

                ' Each series keeps only its non-null samples, so a gap is bridged by a straight
                ' segment rather than breaking the line. ppm and rpm share the fixed scale of 200:
                ' a value of 150 with Altura 250 plots 187.5 pixels above the baseline, rounded to
                ' a whole pixel.
                If Not IsDBNull(Tbaux.Rows(e1)("ppm")) Then
                    pt.X = xan
                    pt.Y = TransY(Tbaux.Rows(e1)("ppm") * Altura / 200)
                    pthr.Add(pt)
                End If
                If Not IsDBNull(Tbaux.Rows(e1)("rpm")) Then
                    pt = New PointF
                    pt.X = xan
                    pt.Y = TransY(Tbaux.Rows(e1)("rpm") * Altura / 200)
                    ptca.Add(pt)
                End If
                If Not IsDBNull(Tbaux.Rows(e1)("wat")) Then
                    pt = New PointF
                    pt.X = xan
                    ' Power and torque divide by the scales chosen above, so whenever the peak
                    ' scan ran, the highest value reaches at most the top grid line.
                    pt.Y = TransY(Tbaux.Rows(e1)("wat") * Altura / MaxPwr)
                    ptpm.Add(pt)
                End If
                If Not IsDBNull(Tbaux.Rows(e1)("watRef")) Then
                    pt = New PointF
                    pt.X = xan
                    pt.Y = TransY(Tbaux.Rows(e1)("watRef") * Altura / MaxPwr)
                    ptpw.Add(pt)
                End If
                If Not IsDBNull(Tbaux.Rows(e1)("torque")) Then
                    pt = New PointF
                    pt.X = xan
                    pt.Y = TransY(Tbaux.Rows(e1)("torque") * Altura / MaxTorke)
                    pttm.Add(pt)
                End If
                If Not IsDBNull(Tbaux.Rows(e1)("torqueRef")) Then
                    pt = New PointF
                    pt.X = xan
                    pt.Y = TransY(Tbaux.Rows(e1)("torqueRef") * Altura / MaxTorke)
                    pttw.Add(pt)
                End If
            Next

            ' A series is drawn only when it has four or more points. Measured lines are drawn
            ' before reference lines, so the reference lines lie on top.
            If pthr.Count > 3 Then G.DrawLines(prHr, pthr.ToArray())
            If ptca.Count > 3 Then G.DrawLines(prCa, ptca.ToArray())
            If ptpm.Count > 3 Then G.DrawLines(prPm, ptpm.ToArray())
            If pttm.Count > 3 Then G.DrawLines(prTm, pttm.ToArray())
            If ptpw.Count > 3 Then G.DrawLines(prPw, ptpw.ToArray())
            If pttw.Count > 3 Then G.DrawLines(prTw, pttw.ToArray())
            ' Releases the pens and fonts created for this frame; the stock Brushes are shared and
            ' are not disposed.
            For Each o As IDisposable In {p1, p2, ftit, fEscala, prHr, prCa, prPm, prPw, prTm, prTw}
                o.Dispose()
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
