Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Newtonsoft.Json

''' <summary>
''' Stands in for the WiFi board (config.txt type 0), the one CardComm drives: a TCP server on
''' 127.0.0.1, port 60000. Each message CardComm sends is one command and gets one reply, sent
''' whole in one piece, as the "OK" of a command is read with a single Receive. STATUS gets CStatus's
''' JSON (heartRate in tenths, distancia in metres, teclas an empty list as no key is pressed),
''' REGISTRO:&lt;t&gt; gets CRegistro's JSON with the samples taken after t (one every 250 ms, the last
''' 10 s kept), and every other command changes the board's state and gets "OK":
''' POT:&lt;W&gt;; CPOT+:&lt;W&gt; and CPOT-:&lt;W&gt; set the power, or with 0 step it up or down; CINCPOT+ and -
''' move the power step; PAR:&lt;N·m&gt;, CPAR+/-:&lt;N·m&gt; and CINCPAR+/- do the same for torque;
''' PEN:&lt;%&gt;, CPEND+/- and CINCPEND+/- for slope; PLATO+/- and PINON+/- change gear; RESET starts
''' a new ride; CFGUSER:weight:height:age:sex:FTP:wheel code:bike weight:chainrings:sprockets
''' takes the rider and bike; PWM:&lt;0..4095&gt; and MAG:&lt;0..16000&gt; set the brake itself.
''' </summary>
Public Class PlacaWifi
    Private Class Muestra
        Public t As Double
        Public p As Double
        Public c As Double
        Public r As Double
        Public v As Double
    End Class

    ' Wheel diameter in mm for CFGUSER's wheel code: 24", 26", 27", 27.5", 29" and 700 mm.
    Private Shared ReadOnly Diametros As Double() = {609.6, 660.4, 685.8, 698.5, 736.6, 698.5}

    Private Ciclista As Ciclista
    Private Muestras As New List(Of Muestra)

    Public Sub New(Ciclista As Ciclista)
        Me.Ciclista = Ciclista
    End Sub

    Public Sub Ejecutar()
        Dim servidor As New TcpListener(IPAddress.Loopback, 60000)
        servidor.Start()
        Console.WriteLine("Placa WiFi: 127.0.0.1:60000")
        Dim muestreo As New Thread(AddressOf Muestrear)
        muestreo.IsBackground = True
        muestreo.Start()
        Do
            Dim cliente As Socket = servidor.AcceptSocket()
            Dim hilo As New Thread(Sub() Atender(cliente))
            hilo.IsBackground = True
            hilo.Start()
        Loop
    End Sub

    Private Sub Muestrear()
        Do
            SyncLock Ciclista
                Ciclista.Avanzar()
                ' Times rounded to the millisecond, so the t that CardComm sends back with Str
                ' matches the sample exactly.
                Muestras.Add(New Muestra With {.t = Math.Round(Ciclista.TiempoTotal, 3), .p = Ciclista.Potencia,
                             .c = Ciclista.Cadencia, .r = Ciclista.Pulso * 10, .v = Ciclista.Velocidad})
                If Muestras.Count > 40 Then Muestras.RemoveAt(0)
            End SyncLock
            Thread.Sleep(250)
        Loop
    End Sub

    Private Sub Atender(cliente As Socket)
        Dim datos(10000) As Byte
        Try
            Do
                Dim n As Integer = cliente.Receive(datos)
                If n = 0 Then Exit Do
                Dim respuesta As String
                SyncLock Ciclista
                    respuesta = Responder(Text.Encoding.ASCII.GetString(datos, 0, n))
                End SyncLock
                cliente.Send(Text.Encoding.ASCII.GetBytes(respuesta))
            Loop
        Catch ex As SocketException
        End Try
        cliente.Close()
    End Sub

    Private Function Responder(orden As String) As String
        Dim partes As String() = orden.Split(":"c)
        Dim v As Double = 0
        If partes.Length > 1 Then v = Val(partes(1))
        Select Case partes(0)
            Case "STATUS"
                Ciclista.Avanzar()
                Return JsonConvert.SerializeObject(Estado())
            Case "REGISTRO"
                Dim nuevas As List(Of Muestra) = Muestras.Where(Function(m) m.t > v).ToList
                Dim tLast As Double = v
                If nuevas.Count > 0 Then tLast = nuevas.Last.t
                Return JsonConvert.SerializeObject(New With {.tLast = tLast, .reg = nuevas})
            Case "POT"
                Ciclista.SetPot(v)
            Case "CPOT+"
                If v <> 0 Then Ciclista.SetPot(v) Else Ciclista.PasoPot(1)
            Case "CPOT-"
                If v <> 0 Then Ciclista.SetPot(v) Else Ciclista.PasoPot(-1)
            Case "CINCPOT+"
                Ciclista.PasoIncPot(1)
            Case "CINCPOT-"
                Ciclista.PasoIncPot(-1)
            Case "PAR"
                Ciclista.SetPar(v)
            Case "CPAR+"
                If v <> 0 Then Ciclista.SetPar(v) Else Ciclista.PasoPar(1)
            Case "CPAR-"
                If v <> 0 Then Ciclista.SetPar(v) Else Ciclista.PasoPar(-1)
            Case "CINCPAR+"
                Ciclista.PasoIncPar(1)
            Case "CINCPAR-"
                Ciclista.PasoIncPar(-1)
            Case "PEN"
                Ciclista.SetPen(v)
            Case "CPEND+"
                Ciclista.PasoPen(1)
            Case "CPEND-"
                Ciclista.PasoPen(-1)
            Case "CINCPEND+"
                Ciclista.PasoIncPen(1)
            Case "CINCPEND-"
                Ciclista.PasoIncPen(-1)
            Case "PLATO+"
                Ciclista.PlatoMas()
            Case "PLATO-"
                Ciclista.PlatoMenos()
            Case "PINON+"
                Ciclista.PinonMas()
            Case "PINON-"
                Ciclista.PinonMenos()
            Case "RESET"
                Ciclista.Reiniciar()
            Case "CFGUSER"
                Ciclista.PesoCiclista = v
                Dim codigo As Integer = CInt(Val(partes(6)))
                If codigo >= 0 And codigo < Diametros.Length Then Ciclista.DiametroRueda = Diametros(codigo)
                Ciclista.PesoBici = Val(partes(7))
                Ciclista.SetBicicleta(partes(8).Split(","c).Select(Function(x) CInt(Val(x))), partes(9).Split(","c).Select(Function(x) CInt(Val(x))))
            Case "PWM"
                Ciclista.SetFreno(v / 4095)
            Case "MAG"
                Ciclista.SetFreno(v / 16000)
        End Select
        Return "OK"
    End Function

    ''' <summary>
    ''' CStatus's fields by name, as CardComm reads them.
    ''' </summary>
    Private Function Estado() As Dictionary(Of String, Object)
        Dim e As New Dictionary(Of String, Object)
        e("heartRate") = Ciclista.Pulso * 10
        e("cadence") = Ciclista.Cadencia
        e("power") = Ciclista.Potencia
        e("par") = Ciclista.Par
        e("parCal") = Ciclista.ParCal
        e("rawPwm") = CInt(Ciclista.Freno * 4095)
        e("rawCampoMagnetico") = CInt(Ciclista.Freno * 16000)
        e("consignaW") = CInt(Ciclista.ConsignaPot)
        e("incrementoW") = CInt(Ciclista.IncPot)
        e("consignaP") = Ciclista.ConsignaPar
        e("incrementoP") = Ciclista.IncPar
        e("consignaS") = Ciclista.ConsignaPen
        e("incrementoS") = Ciclista.IncPen
        e("kcal") = Ciclista.Kcal
        e("teclas") = New List(Of Integer)
        e("speed") = Ciclista.Velocidad
        e("plato") = Ciclista.Platos(Ciclista.Plato)
        e("pinon") = Ciclista.Pinones(Ciclista.Pinon)
        e("distancia") = Ciclista.Distancia
        e("slope") = Ciclista.Pendiente
        e("Reg_TotPulsos") = CInt(Ciclista.Pulsos)
        e("Reg_TotTime") = CInt(Ciclista.TiempoTotal)
        e("Reg_TotMarcha") = CInt(Ciclista.TiempoMarcha)
        e("Reg_TotStart") = Ciclista.Arranques
        Return e
    End Function
End Class
