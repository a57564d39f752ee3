Imports System.IO

''' <summary>
''' Stand-in for the trainer's control boards, run as
'''   mono Board.exe &lt;board type 0..3&gt; &lt;cadence rpm&gt; &lt;heart rate bpm&gt; [serial device path, for types 1-3]
''' Type 0 is the WiFi board on TCP 127.0.0.1:60000, 1 the PWM board, 2 the classic board and 3
''' the W3 board; the serial ones talk through the given device, the stand-in's end of a pty pair.
''' It runs until it is stopped.
''' </summary>
Module Program
    Sub Main(args As String())
        If args.Length < 3 OrElse (args(0) <> "0" And args.Length < 4) Then
            Console.WriteLine("Uso: mono Board.exe <tipo de placa 0..3> <cadencia rpm> <pulso ppm> [puerto serie, tipos 1-3]")
            Environment.Exit(1)
        End If
        ' Val reads a period as the decimal separator whatever the culture.
        Dim Ciclista As New Ciclista(Val(args(1)), Val(args(2)))
        Select Case args(0)
            Case "0"
                Call New PlacaWifi(Ciclista).Ejecutar()
            Case "1"
                Call New PlacaPwm(Ciclista, New EnlaceSerie(args(3))).Ejecutar()
            Case "2"
                Call New PlacaClasica(Ciclista, New EnlaceSerie(args(3))).Ejecutar()
            Case "3"
                Call New PlacaW3(Ciclista, New EnlaceSerie(args(3))).Ejecutar()
        End Select
    End Sub
End Module

''' <summary>
''' The serial boards' end of the link. A pty is opened as a plain file, one stream to read and
''' one to write, so that reading can block on one thread while others write. The baud rate is
''' the program side's concern; a pty carries the bytes as they are.
''' </summary>
Public Class EnlaceSerie
    Private Lectura As FileStream
    Private Escritura As FileStream

    Public Sub New(Ruta As String)
        Lectura = New FileStream(Ruta, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
        Escritura = New FileStream(Ruta, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        Console.WriteLine("Puerto: " & Ruta)
    End Sub

    ''' <summary>
    ''' Waits for bytes from the program and returns what has come. The board stops when the link
    ''' closes.
    ''' </summary>
    Public Function Leer() As String
        Dim datos(1023) As Byte
        Dim n As Integer = Lectura.Read(datos, 0, datos.Length)
        If n = 0 Then End
        Return Text.Encoding.ASCII.GetString(datos, 0, n)
    End Function

    Public Sub Enviar(St As String)
        Dim datos As Byte() = Text.Encoding.ASCII.GetBytes(St)
        SyncLock Escritura
            Escritura.Write(datos, 0, datos.Length)
            Escritura.Flush()
        End SyncLock
    End Sub

    Public Shared Function Trama(St As String) As String
        Return Chr(2) & St & Chr(3)
    End Function
End Class
