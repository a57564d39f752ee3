''' <summary>
''' The rider and the brake that the four board stand-ins share. The rider pedals at a fixed
''' cadence with a fixed heart rate, both from the command line. The brake holds the mode and
''' target that the program sent: "POT" power in W, "PAR" torque in N·m, "PEN" slope in %, or
''' "FRENO" a raw brake level from 0 to 1. Power, torque, speed, slope and distance follow from
''' that mode, the gear and the cadence each time Avanzar runs.
''' </summary>
Public Class Ciclista
    ' Torque at full brake, so a raw level of 0.5 at 90 rpm gives 50 N·m and about 471 W.
    Public Const ParMaximo As Double = 100

    Public Cadencia As Double
    Public Pulso As Double

    Public Modo As String = "POT"
    Public ConsignaPot As Double = 0
    Public IncPot As Double = 10
    Public ConsignaPar As Double = 0
    Public IncPar As Double = 1
    Public ConsignaPen As Double = 0
    Public IncPen As Double = 0.5
    Public Freno As Double = 0

    ' Tooth counts; Plato and Pinon are indexes into them. Wheel diameter in mm, weights in kg.
    Public Platos As List(Of Integer) = {39, 53}.ToList
    Public Pinones As List(Of Integer) = {12, 13, 14, 15, 16, 17, 19, 21, 23, 25, 29}.ToList
    Public Plato As Integer = 0
    Public Pinon As Integer = 4
    Public DiametroRueda As Double = 685
    Public PesoCiclista As Double = 75
    Public PesoBici As Double = 10

    Public Potencia As Double
    Public Par As Double
    ' Brake heat as a torque: Par seen through a 200 s lag.
    Public ParCal As Double
    ' km/h, %, m.
    Public Velocidad As Double
    Public Pendiente As Double
    Public Distancia As Double
    Public Kcal As Double
    ' Lifetime counters: four cadence pulses a crank revolution, seconds on, seconds pedalling,
    ' and the times pedalling started.
    Public Pulsos As Double
    Public TiempoTotal As Double
    Public TiempoMarcha As Double
    Public Arranques As Integer

    Private TAnterior As DateTime = DateTime.Now
    Private Pedaleando As Boolean = False

    Public Sub New(Cadencia As Double, Pulso As Double)
        Me.Cadencia = Cadencia
        Me.Pulso = Pulso
        Avanzar()
    End Sub

    ''' <summary>
    ''' Brings the ride up to now: works out power and torque from the mode, then adds the time
    ''' since the last call to distance, energy and the counters.
    ''' </summary>
    Public Sub Avanzar()
        Dim ahora As DateTime = DateTime.Now
        Dim dt As Double = ahora.Subtract(TAnterior).TotalSeconds
        TAnterior = ahora

        Dim w As Double = Cadencia * 2 * Math.PI / 60
        ' m/s: crank turns times the gear ratio times the wheel's circumference.
        Dim v As Double = Cadencia / 60 * Relacion() * Math.PI * DiametroRueda / 1000

        If Cadencia > 0 Then
            Select Case Modo
                Case "POT"
                    Potencia = ConsignaPot
                    Par = Potencia / w
                Case "PAR"
                    Par = ConsignaPar
                    Potencia = Par * w
                Case "PEN"
                    Potencia = PotenciaPendiente(v, ConsignaPen)
                    Par = Potencia / w
                Case Else
                    Par = Freno * ParMaximo
                    Potencia = Par * w
            End Select
        Else
            Potencia = 0
            Par = 0
        End If
        If Modo = "PEN" Then Pendiente = ConsignaPen Else Pendiente = PendientePotencia(v, Potencia)
        If Modo <> "FRENO" Then Freno = Math.Min(1, Par / ParMaximo)

        ParCal += (Par - ParCal) * Math.Min(1, dt / 200)
        Velocidad = v * 3.6
        Distancia += v * dt
        ' About 1 kcal eaten for each kJ of work, at a body efficiency near 24 %.
        Kcal += Potencia * dt / 1000
        Pulsos += 4 * Cadencia / 60 * dt
        TiempoTotal += dt
        If Cadencia > 0 Then TiempoMarcha += dt
        If Cadencia > 0 And Not Pedaleando Then Arranques += 1
        Pedaleando = Cadencia > 0
    End Sub

    ' Road power at v m/s on a slope in %: climbing and rolling (0.005) on rider plus bike, and
    ' air (CdA 0.4 m², 1.2 kg/m³). Downhill it never goes below 0.
    Private Function PotenciaPendiente(v As Double, pendiente As Double) As Double
        Dim p As Double = v * (PesoCiclista + PesoBici) * 9.81 * (pendiente / 100 + 0.005) + 0.6 * 0.4 * v * v * v
        Return Math.Max(0, p)
    End Function

    ' The slope on which the given power holds v m/s; the inverse of PotenciaPendiente, within
    ' -30 to 30 %.
    Private Function PendientePotencia(v As Double, potencia As Double) As Double
        If v = 0 Then Return 0
        Dim s As Double = 100 * ((potencia / v - 0.6 * 0.4 * v * v) / ((PesoCiclista + PesoBici) * 9.81) - 0.005)
        Return Math.Max(-30, Math.Min(30, s))
    End Function

    Public Function Relacion() As Double
        Return Platos(Plato) / Pinones(Pinon)
    End Function

    ''' <summary>
    ''' Pulse period as the PWM and classic boards count it: rpm = 30300 / period, 0 when still.
    ''' </summary>
    Public Function PeriodoCadencia() As Integer
        If Cadencia = 0 Then Return 0
        Return CInt(30300 / Cadencia)
    End Function

    ''' <summary>
    ''' A new ride: distance and energy back to 0. The lifetime counters go on.
    ''' </summary>
    Public Sub Reiniciar()
        Distancia = 0
        Kcal = 0
    End Sub

    Public Sub SetPot(v As Double)
        Modo = "POT"
        ConsignaPot = v
    End Sub
    Public Sub SetPar(v As Double)
        Modo = "PAR"
        ConsignaPar = v
    End Sub
    Public Sub SetPen(v As Double)
        Modo = "PEN"
        ConsignaPen = v
    End Sub
    Public Sub SetFreno(nivel As Double)
        Modo = "FRENO"
        Freno = Math.Max(0, Math.Min(1, nivel))
    End Sub

    ' Sentido is 1 for up and -1 for down. Targets move by their step and never go below 0 (slope
    ' stays within -30 to 30 %); steps move by 1 W or 0.1 and stay positive.
    Public Sub PasoPot(Sentido As Integer)
        SetPot(Math.Max(0, ConsignaPot + Sentido * IncPot))
    End Sub
    Public Sub PasoIncPot(Sentido As Integer)
        IncPot = Math.Max(1, IncPot + Sentido)
    End Sub
    Public Sub PasoPar(Sentido As Integer)
        SetPar(Math.Max(0, ConsignaPar + Sentido * IncPar))
    End Sub
    Public Sub PasoIncPar(Sentido As Integer)
        IncPar = Math.Max(0.1, Math.Round(IncPar + Sentido * 0.1, 1))
    End Sub
    Public Sub PasoPen(Sentido As Integer)
        SetPen(Math.Max(-30, Math.Min(30, ConsignaPen + Sentido * IncPen)))
    End Sub
    Public Sub PasoIncPen(Sentido As Integer)
        IncPen = Math.Max(0.1, Math.Round(IncPen + Sentido * 0.1, 1))
    End Sub

    ''' <summary>
    ''' Takes the bike's chainrings and sprockets; zeros are empty slots. The chosen indexes stay
    ''' inside the new lists.
    ''' </summary>
    Public Sub SetBicicleta(nuevosPlatos As IEnumerable(Of Integer), nuevosPinones As IEnumerable(Of Integer))
        Dim pl As List(Of Integer) = nuevosPlatos.Where(Function(x) x > 0).ToList
        Dim pi As List(Of Integer) = nuevosPinones.Where(Function(x) x > 0).ToList
        If pl.Count > 0 Then Platos = pl
        If pi.Count > 0 Then Pinones = pi
        Plato = Math.Min(Plato, Platos.Count - 1)
        Pinon = Math.Min(Pinon, Pinones.Count - 1)
    End Sub

    Public Sub PlatoMas()
        If Plato < Platos.Count - 1 Then Plato += 1
    End Sub
    Public Sub PlatoMenos()
        If Plato > 0 Then Plato -= 1
    End Sub
    Public Sub PinonMas()
        If Pinon < Pinones.Count - 1 Then Pinon += 1
    End Sub
    Public Sub PinonMenos()
        If Pinon > 0 Then Pinon -= 1
    End Sub

    ''' <summary>
    ''' Moves to the nearest harder (Sentido 1) or easier (-1) ratio among all chainring and
    ''' sprocket pairs; at the end of the range nothing changes.
    ''' </summary>
    Public Sub Cambio(Sentido As Integer)
        Dim actual As Double = Relacion()
        Dim mejor As Double = Double.MaxValue
        For i As Integer = 0 To Platos.Count - 1
            For j As Integer = 0 To Pinones.Count - 1
                Dim d As Double = (Platos(i) / Pinones(j) - actual) * Sentido
                If d > 0 And d < mejor Then
                    mejor = d
                    Plato = i
                    Pinon = j
                End If
            Next
        Next
    End Sub
End Class
