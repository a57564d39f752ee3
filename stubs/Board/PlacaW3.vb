Imports System.Threading
Imports Newtonsoft.Json

''' <summary>
''' Stands in for the W3 board (config.txt type 3), the one CardCommW3 drives over a serial link
''' at 115200 baud: text commands, each ending in CR LF, and flat JSON objects back. YW &lt;W&gt;
''' sets the power and YW1 to YW4 step it up and down and move the step; YP &lt;N·m&gt; and YP1 to
''' YP4 do the same for torque, YS &lt;%&gt; and YS1 to YS4 for slope; XPIU and XPID move the
''' sprocket, XPLU and XPLD the chainring, XRLU and XRLD the ratio; ZU weight height takes the
''' rider, ZB weight wheel diameter and 3 chainrings and 11 sprockets the bike (zeros are empty
''' slots); B &lt;0..4095&gt; sets the brake itself; CRST starts a new ride; S? is answered with one
''' {"hr_canal"} for the one heart-rate strap it hears, and SS &lt;n&gt; picks the channel (0 is the
''' strap, any other hears nothing); /? is answered with the rider and bike it holds. ZP and the
''' KKK that comes with every refresh carry nothing it simulates. The scan's STX "@0040" ETX gets
''' STX "@73FFFF" ETX, the scan's other mark, as this board sends no @63. Once the program has
''' spoken to it, every 250 ms it sends the frame of what it measures: hr, cad, speed (km/h),
''' dist (km), slope, plato and pinon (teeth), pwm and mg_raw (0..4095), the torques par_est,
''' par_sat, par_cal and par_c, par_i, the targets and steps pot_c, pot_i, pen_c, pen_i, the
''' counters reg_pulsos, reg_time, reg_marcha and, last, pot_est, on which CardCommW3 logs a
''' sample of the values before it.
''' </summary>
Public Class PlacaW3
    Private Ciclista As Ciclista
    Private Enlace As EnlaceSerie
    Private Buffer As String = ""
    Private Hablado As Boolean = False
    Private Canal As Integer = 0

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
                    st = JsonConvert.SerializeObject(Medidas())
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

    ' Takes the scan's handshake and the complete lines off Buffer.
    Private Sub Procesar()
        Dim ini As Integer = Buffer.IndexOf(Chr(2) & "@0040" & Chr(3))
        If ini >= 0 Then
            Buffer = Buffer.Remove(ini, 7)
            Enlace.Enviar(EnlaceSerie.Trama("@73FFFF"))
        End If
        Do
            Dim fin As Integer = Buffer.IndexOf(vbLf)
            If fin < 0 Then Exit Sub
            Dim linea As String = Buffer.Substring(0, fin).Trim()
            Buffer = Buffer.Substring(fin + 1)
            If linea <> "" Then Ordenar(linea)
        Loop
    End Sub

    Private Sub Ordenar(linea As String)
        Dim partes As String() = linea.Split(" "c)
        Dim v As Double = 0
        If partes.Length > 1 Then v = Val(partes(1))
        Select Case partes(0)
            Case "YW" : Ciclista.SetPot(v)
            Case "YW1" : Ciclista.PasoPot(1)
            Case "YW2" : Ciclista.PasoPot(-1)
            Case "YW3" : Ciclista.PasoIncPot(1)
            Case "YW4" : Ciclista.PasoIncPot(-1)
            Case "YP" : Ciclista.SetPar(v)
            Case "YP1" : Ciclista.PasoPar(1)
            Case "YP2" : Ciclista.PasoPar(-1)
            Case "YP3" : Ciclista.PasoIncPar(1)
            Case "YP4" : Ciclista.PasoIncPar(-1)
            Case "YS" : Ciclista.SetPen(v)
            Case "YS1" : Ciclista.PasoPen(1)
            Case "YS2" : Ciclista.PasoPen(-1)
            Case "YS3" : Ciclista.PasoIncPen(1)
            Case "YS4" : Ciclista.PasoIncPen(-1)
            Case "XPIU" : Ciclista.PinonMas()
            Case "XPID" : Ciclista.PinonMenos()
            Case "XPLU" : Ciclista.PlatoMas()
            Case "XPLD" : Ciclista.PlatoMenos()
            Case "XRLU" : Ciclista.Cambio(1)
            Case "XRLD" : Ciclista.Cambio(-1)
            Case "ZU"
                Ciclista.PesoCiclista = v
            Case "ZB"
                Ciclista.PesoBici = v
                Ciclista.DiametroRueda = Val(partes(2))
                Dim n As List(Of Integer) = partes.Select(Function(x) CInt(Val(x))).ToList
                Ciclista.SetBicicleta(n.Skip(3).Take(3), n.Skip(6))
            Case "B" : Ciclista.SetFreno(v / 4095)
            Case "CRST" : Ciclista.Reiniciar()
            Case "S?" : Enlace.Enviar("{""hr_canal"":""Banda 1""}")
            Case "SS" : Canal = CInt(v)
            Case "/?"
                Dim c As New Dictionary(Of String, Object)
                c("usu_peso") = Ciclista.PesoCiclista
                c("bk_peso") = Ciclista.PesoBici
                c("bk_diam") = Ciclista.DiametroRueda
                For i As Integer = 0 To 2
                    c("p" & i) = If(i < Ciclista.Platos.Count, Ciclista.Platos(i), 0)
                Next
                Enlace.Enviar(JsonConvert.SerializeObject(c))
        End Select
    End Sub

    Private Function Medidas() As Dictionary(Of String, Object)
        Dim m As New Dictionary(Of String, Object)
        m("hr") = If(Canal = 0, Ciclista.Pulso, 0)
        m("cad") = Ciclista.Cadencia
        m("speed") = Ciclista.Velocidad
        m("dist") = Ciclista.Distancia / 1000
        m("slope") = Ciclista.Pendiente
        m("plato") = Ciclista.Platos(Ciclista.Plato)
        m("pinon") = Ciclista.Pinones(Ciclista.Pinon)
        m("pwm") = CInt(Ciclista.Freno * 4095)
        m("mg_raw") = CInt(Ciclista.Freno * 4095)
        m("par_est") = Ciclista.Par
        m("par_sat") = Ciclista.Par
        m("par_cal") = Ciclista.ParCal
        m("par_c") = Ciclista.ConsignaPar
        m("par_i") = Ciclista.IncPar
        m("pot_c") = CInt(Ciclista.ConsignaPot)
        m("pot_i") = CInt(Ciclista.IncPot)
        m("pen_c") = Ciclista.ConsignaPen
        m("pen_i") = Ciclista.IncPen
        m("reg_pulsos") = CInt(Ciclista.Pulsos)
        m("reg_time") = CInt(Ciclista.TiempoTotal)
        m("reg_marcha") = CInt(Ciclista.TiempoMarcha)
        m("pot_est") = CInt(Ciclista.Potencia)
        Return m
    End Function
End Class
