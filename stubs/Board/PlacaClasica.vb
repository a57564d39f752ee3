Imports System.Threading

''' <summary>
''' Stands in for the classic board (config.txt type 2), the one CardCommClassic drives over a
''' serial link at 19200 baud. It answers the handshake STX "@0040" ETX (the scan's and the
''' driver's) with an @63 frame, and "?" with the version @76 and the serial number @6E (one
''' digit in each hex byte pair, the serial's after two spare characters), the calibration
''' factors @77 low, @78 high and @79 huge (two hex digits), and the counters @80 pulses, @81
''' seconds on, @82 seconds pedalling and @83 starts (ten decimal digits). Chr(5) and four digits
''' set the brake (0 to 2550); + and - move the low factor, * and / the high one, x and y the huge
''' one; V and two digits set the version and S and four digits the serial number. While the
''' program speaks to it (the driver sends the brake every 100 ms) it sends an @63 frame at each
''' of the four cadence pulses of a crank revolution, with the pulse period (rpm = 30300 /
''' period) in four hex digits, and the heart rate once a second as @70 (two hex digits). Power,
''' torque, speed and slope are the driver's own reckoning from the pulses, so the board sends
''' none of them. It has no keys, so it sends no @62.
''' </summary>
Public Class PlacaClasica
    Private Ciclista As Ciclista
    Private Enlace As EnlaceSerie
    Private Buffer As String = ""
    Private UltimaOrden As DateTime = DateTime.MinValue
    Private UltimoPulso As DateTime = DateTime.MinValue

    Private Version As String = "10"
    Private Serie As String = "1234"
    Private FactorBajo As Integer = 80
    Private FactorAlto As Integer = 120
    Private FactorMaximo As Integer = 100

    Public Sub New(Ciclista As Ciclista, Enlace As EnlaceSerie)
        Me.Ciclista = Ciclista
        Me.Enlace = Enlace
    End Sub

    Public Sub Ejecutar()
        Dim lector As New Thread(AddressOf Leer)
        lector.IsBackground = True
        lector.Start()
        Do
            Dim espera As Integer = 250
            SyncLock Ciclista
                Ciclista.Avanzar()
                ' A quarter of a crank revolution: 15000 / rpm ms.
                If Ciclista.Cadencia > 0 Then espera = CInt(15000 / Ciclista.Cadencia)
            End SyncLock
            Thread.Sleep(espera)
            ' A board's frames are lost while nobody listens; a pty would keep them for the next
            ' program instead, so the board keeps quiet then.
            If DateTime.Now.Subtract(UltimaOrden).TotalSeconds < 2 Then
                Dim st As String = ""
                If Ciclista.Cadencia > 0 Then st &= EnlaceSerie.Trama("@63" & Ciclista.PeriodoCadencia.ToString("X4"))
                If DateTime.Now.Subtract(UltimoPulso).TotalSeconds >= 1 Then
                    st &= EnlaceSerie.Trama("@70" & CInt(Math.Min(255, Ciclista.Pulso)).ToString("X2"))
                    UltimoPulso = DateTime.Now
                End If
                If st <> "" Then Enlace.Enviar(st)
            End If
        Loop
    End Sub

    Private Sub Leer()
        Do
            Dim llegado As String = Enlace.Leer()
            SyncLock Ciclista
                Buffer &= llegado
                UltimaOrden = DateTime.Now
                Procesar()
            End SyncLock
        Loop
    End Sub

    ' Each command starts with its own character: STX runs to ETX, Chr(5), V and S run to the CR
    ' that the driver puts after every command, and the rest are one character. CR, LF and the
    ' 0x11 and 0x12 that follow the handshake and the V and S writes carry nothing.
    Private Sub Procesar()
        Do While Buffer <> ""
            Select Case Buffer(0)
                Case Chr(2)
                    Dim fin As Integer = Buffer.IndexOf(Chr(3))
                    If fin < 0 Then Exit Sub
                    If Buffer.Substring(1, fin - 1) = "@0040" Then Enlace.Enviar(EnlaceSerie.Trama("@63" & Ciclista.PeriodoCadencia.ToString("X4")))
                    Buffer = Buffer.Substring(fin + 1)
                    Continue Do
                Case Chr(5), "V"c, "S"c
                    Dim fin As Integer = Buffer.IndexOf(vbCr)
                    If fin < 0 Then Exit Sub
                    Dim valor As String = Buffer.Substring(1, fin - 1)
                    Select Case Buffer(0)
                        Case Chr(5) : Ciclista.SetFreno(Val(valor) / 2550)
                        Case "V"c : Version = valor
                        Case "S"c : Serie = valor
                    End Select
                    Buffer = Buffer.Substring(fin + 1)
                    Continue Do
                Case "?"c : Enlace.Enviar(Informe())
                Case "+"c : FactorBajo = Math.Min(255, FactorBajo + 1)
                Case "-"c : FactorBajo = Math.Max(0, FactorBajo - 1)
                Case "*"c : FactorAlto = Math.Min(255, FactorAlto + 1)
                Case "/"c : FactorAlto = Math.Max(0, FactorAlto - 1)
                Case "x"c : FactorMaximo = Math.Min(255, FactorMaximo + 1)
                Case "y"c : FactorMaximo = Math.Max(0, FactorMaximo - 1)
            End Select
            Buffer = Buffer.Substring(1)
        Loop
    End Sub

    ' Each digit of the version and the serial number goes as one byte in two hex digits, "12"
    ' as "0102".
    Private Function Digitos(St As String, Cuantos As Integer) As String
        Dim r As String = ""
        For i As Integer = 0 To Cuantos - 1
            r &= (Asc(St(i)) - 48).ToString("X2")
        Next
        Return r
    End Function

    Private Function Informe() As String
        Ciclista.Avanzar()
        Return EnlaceSerie.Trama("@76" & Digitos(Version, 2)) &
            EnlaceSerie.Trama("@77" & FactorBajo.ToString("X2")) &
            EnlaceSerie.Trama("@78" & FactorAlto.ToString("X2")) &
            EnlaceSerie.Trama("@79" & FactorMaximo.ToString("X2")) &
            EnlaceSerie.Trama("@6E00" & Digitos(Serie, 4)) &
            EnlaceSerie.Trama("@80" & CLng(Ciclista.Pulsos).ToString("0000000000")) &
            EnlaceSerie.Trama("@81" & CLng(Ciclista.TiempoTotal).ToString("0000000000")) &
            EnlaceSerie.Trama("@82" & CLng(Ciclista.TiempoMarcha).ToString("0000000000")) &
            EnlaceSerie.Trama("@83" & Ciclista.Arranques.ToString("0000000000"))
    End Function
End Class
