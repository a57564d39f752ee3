Imports System.Threading

''' <summary>
''' Stands in for the PWM board (config.txt type 1), the one CardCommSerial drives over a serial
''' link at 19200 baud. It takes the &lt;...&gt; commands CardCommSerial writes, each followed by CR LF:
''' W0:&lt;W&gt; sets the power, W1 and W2 step it up and down, W3 and W4 move the step; T0:&lt;tenths of
''' N·m&gt; and T1 to T4 do the same for torque; N&lt;tenths of %&gt; sets the slope; B0 and B1 move the
''' chainring, B2 and B3 the sprocket, B5 and B6 the ratio; R starts a new ride; O weight:height
''' takes the rider; Q weight:wheel diameter:3 chainrings:17 sprockets takes the bike (zeros are
''' empty slots); P&lt;0..2550&gt; sets the brake itself. M, X and U carry nothing it simulates. The
''' scan's STX "@0040" ETX gets an @63 frame. Once the program has spoken to it, every 250 ms it
''' sends the STX...ETX frames that CardCommSerial parses: @63 the cadence pulse period (rpm =
''' 30300 / period, four hex digits), @70 the heart rate (two hex digits), B the brake PWM, D and
''' E the torque set and the brake heat torque (hundredths of N·m), F torque:target:step
''' (hundredths, tenths, tenths), G power:target:step (tenths of W, W, W), J chainring:sprocket:
''' speed (teeth, teeth, tenths of km/h), K slope (hundredths of %) and L distance (m).
''' </summary>
Public Class PlacaPwm
    Private Ciclista As Ciclista
    Private Enlace As EnlaceSerie
    Private Buffer As String = ""
    Private Hablado As Boolean = False

    Public Sub New(Ciclista As Ciclista, Enlace As EnlaceSerie)
        Me.Ciclista = Ciclista
        Me.Enlace = Enlace
    End Sub

    Public Sub Ejecutar()
        Dim lector As New Thread(AddressOf Leer)
        lector.IsBackground = True
        lector.Start()
        Do
            Thread.Sleep(250)
            If Hablado Then
                Dim st As String
                SyncLock Ciclista
                    Ciclista.Avanzar()
                    st = Tramas()
                End SyncLock
                Enlace.Enviar(st)
            End If
        Loop
    End Sub

    Private Sub Leer()
        Do
            Dim llegado As String = Enlace.Leer()
            SyncLock Ciclista
                Buffer &= llegado
                Hablado = True
                Procesar()
            End SyncLock
        Loop
    End Sub

    ' Takes the complete STX...ETX frames and <...> commands off the front of Buffer; anything
    ' else between them (CR LF) is dropped.
    Private Sub Procesar()
        Do
            Dim ini As Integer = Buffer.IndexOfAny({Chr(2), "<"c})
            If ini < 0 Then
                Buffer = ""
                Exit Sub
            End If
            Buffer = Buffer.Substring(ini)
            Dim fin As Integer = Buffer.IndexOf(If(Buffer(0) = Chr(2), Chr(3), ">"c))
            If fin < 0 Then Exit Sub
            Dim orden As String = Buffer.Substring(1, fin - 1)
            If Buffer(0) = Chr(2) Then
                If orden = "@0040" Then Enlace.Enviar(EnlaceSerie.Trama("@63" & Ciclista.PeriodoCadencia.ToString("X4")))
            ElseIf orden <> "" Then
                Ordenar(orden)
            End If
            Buffer = Buffer.Substring(fin + 1)
        Loop
    End Sub

    Private Sub Ordenar(orden As String)
        Dim resto As String = orden.Substring(1)
        Dim campos As String() = resto.Split(":"c)
        Select Case orden.Substring(0, 1)
            Case "W"
                Select Case campos(0)
                    Case "0" : Ciclista.SetPot(Val(campos(1)))
                    Case "1" : Ciclista.PasoPot(1)
                    Case "2" : Ciclista.PasoPot(-1)
                    Case "3" : Ciclista.PasoIncPot(1)
                    Case "4" : Ciclista.PasoIncPot(-1)
                End Select
            Case "T"
                Select Case campos(0)
                    Case "0" : Ciclista.SetPar(Val(campos(1)) / 10)
                    Case "1" : Ciclista.PasoPar(1)
                    Case "2" : Ciclista.PasoPar(-1)
                    Case "3" : Ciclista.PasoIncPar(1)
                    Case "4" : Ciclista.PasoIncPar(-1)
                End Select
            Case "N"
                Ciclista.SetPen(Val(resto) / 10)
            Case "B"
                Select Case resto
                    Case "0" : Ciclista.PlatoMas()
                    Case "1" : Ciclista.PlatoMenos()
                    Case "2" : Ciclista.PinonMas()
                    Case "3" : Ciclista.PinonMenos()
                    Case "5" : Ciclista.Cambio(1)
                    Case "6" : Ciclista.Cambio(-1)
                End Select
            Case "R"
                Ciclista.Reiniciar()
            Case "O"
                Ciclista.PesoCiclista = Val(campos(0))
            Case "Q"
                Ciclista.PesoBici = Val(campos(0))
                Ciclista.DiametroRueda = Val(campos(1))
                Dim n As List(Of Integer) = campos.Select(Function(x) CInt(Val(x))).ToList
                Ciclista.SetBicicleta(n.Skip(2).Take(3), n.Skip(5))
            Case "P"
                Ciclista.SetFreno(Val(resto) / 2550)
        End Select
    End Sub

    Private Function Tramas() As String
        Dim c As Ciclista = Ciclista
        Return EnlaceSerie.Trama("@63" & c.PeriodoCadencia.ToString("X4")) &
            EnlaceSerie.Trama("@70" & CInt(Math.Min(255, c.Pulso)).ToString("X2")) &
            EnlaceSerie.Trama("B" & CInt(c.Freno * 2550)) &
            EnlaceSerie.Trama("D" & CInt(c.Par * 100)) &
            EnlaceSerie.Trama("E" & CInt(c.ParCal * 100)) &
            EnlaceSerie.Trama("F" & CInt(c.Par * 100) & ":" & CInt(c.ConsignaPar * 10) & ":" & CInt(c.IncPar * 10)) &
            EnlaceSerie.Trama("G" & CInt(c.Potencia * 10) & ":" & CInt(c.ConsignaPot) & ":" & CInt(c.IncPot)) &
            EnlaceSerie.Trama("J" & c.Platos(c.Plato) & ":" & c.Pinones(c.Pinon) & ":" & CInt(c.Velocidad * 10)) &
            EnlaceSerie.Trama("K" & CInt(c.Pendiente * 100)) &
            EnlaceSerie.Trama("L" & CInt(c.Distancia))
    End Function
End Class
